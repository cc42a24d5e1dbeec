Imports System.Net

Module mdlFunctions
    ''' <summary>
    ''' Folder that the display templates (DefaultSe.htm, Default.htm, submit.htm) and the recipe
    ''' pictures (images\&lt;uid&gt;.jpg) are read from. VisaRecept and SubmitRecept build paths by
    ''' appending a backslash and a file name to it.
    ''' </summary>
    Public sUserPath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Velvelix\Cookbook"
    ''' <summary>
    ''' Holds the user settings used throughout the module: language (Sprak), the last selected
    ''' category position and recipe uid, the rating-submission choice, the mail address and the
    ''' number of latest recipes to list.
    ''' </summary>
    Public objUserInfo As New UserInfo
    ''' <summary>
    ''' The recipe row last loaded by VisaRecept from objRs.GetRecept: a two-dimensional array
    ''' indexed (column, 0). Columns read here: 0 uid, 1 title, 2 servings, 3 time, 4 ingredients, 5
    ''' instructions, 6 own rating, 9 favourite flag, 10 category uid, 11 web rating, 14 e-mail, 15
    ''' homepage, 16 name. Columns 7, 8, 12 and 13 steer rating and recipe submission. Most users
    ''' check IsArray first, because it is Nothing until assigned.
    ''' </summary>
    Public arrRecept As Array

    Public iLastSelectedRecept As Integer
    ''' <summary>
    ''' Set to 1 by SetReceptRanking, to 3 by SubmitRecept and to 5 by CheckForUpdate, each time
    ''' just before browserUpdater is given work, so the value tells which of these requests was
    ''' started last.
    ''' </summary>
    Public iWebUpdaterStatus As Integer
    Public arrFavoriter As Array
    Public bNewRecipe As Boolean

    Public bVisaRecept As Boolean = False
    ''' <summary>
    ''' Search text shared with VisaRecept, which rewrites it in place on every call and splits it
    ''' into the words to highlight.
    ''' </summary>
    Public sSearchWord As String
    Public bDragDrop As Boolean
    ''' <summary>
    ''' Set by VisaRecept: 1 when the calendar button is checked, 0 when the recipe browser is
    ''' brought to the front.
    ''' </summary>
    Public iCurrentWindow As Integer
    Public bLoad As Boolean = False
    ''' <summary>
    ''' The single database object; every query, update and count in this module goes through it.
    ''' </summary>
    Public objRs As New ReceptDatabas
    Public dDatum As Date = Date.Today
    Public bSelectSprak As Boolean

    ''' <summary>
    ''' Rebuilds treeViewRecept from the database. Roots are added in a fixed order: index 0 is
    ''' cookbooks, 1 is favourites and 2 is latest recipes, and other methods reach them by these
    ''' indices. Child keys are a one-character prefix plus a uid: "1" for a category, "2" for a
    ''' recipe under cookbooks or latest, "4" for a recipe under favourites. Category 7 gets key
    ''' "17" and recipe 42 gets "242"; Mid(key, 2) gives the uid back. At the end it restores the
    ''' selection kept in objUserInfo.
    ''' </summary>
    Sub ListaKategorier()
        Dim arrKategorier As Array
        Dim x As Integer
        Dim y As Integer
        ' Category index and row index of the remembered recipe in the tree. Both stay -1 when
        ' that recipe is not among the listed rows, and then the later selection attempt fails and
        ' falls into its Catch.
        Dim iFound As Integer = -1
        Dim jFound As Integer = -1
        ' The first favourite met in a category creates that category's node under Favourites.
        ' iFav counts those nodes, so Nodes(iFav) is always the node just created.
        Dim bFirstFav As Boolean = False
        Dim iFav As Integer = -1

        ' The INNER JOIN with HAVING Count > 0 returns only categories that hold at least one
        ' recipe. Each row is (uid, name, recipe count), sorted by name and indexed (column, row).
        ' If the result is not an array, UBound below throws and the empty Catch leaves just the
        ' three roots.
        arrKategorier = objRs.GetRecordset("SELECT tblKategorier.uid, tblKategorier.Kategori, Count(tblRecept.Kategori) AS CountOfKategori FROM tblKategorier INNER JOIN tblRecept ON tblKategorier.uid = tblRecept.Kategori GROUP BY tblKategorier.uid, tblKategorier.Kategori Having (((Count(tblRecept.kategori)) > 0)) ORDER BY tblKategorier.Kategori;")

        With frmMain
            .treeViewRecept.BeginUpdate()
            .treeViewRecept.Nodes.Clear()

            Select Case objUserInfo.Sprak
                Case enumSprak.Svenska
                    .treeViewRecept.Nodes.Add("0", "Kokböcker", 0, 0)
                    .treeViewRecept.Nodes.Add("3", "Favoriter", 0, 0)
                    .treeViewRecept.Nodes.Add("5", "Senaste recepten", 0, 0)
                Case enumSprak.Engelska
                    .treeViewRecept.Nodes.Add("0", "Cookbooks", 0, 0)
                    .treeViewRecept.Nodes.Add("3", "Favorites", 0, 0)
                    .treeViewRecept.Nodes.Add("5", "Latest recipes", 0, 0)
            End Select
            ' Any exception ends the build at that point. Nodes already added stay, and EndUpdate
            ' still runs after the Catch.
            Try
                For x = 0 To UBound(arrKategorier, 2)
                    ' This local arrRecept hides the module field of the same name, so listing the
                    ' tree never replaces the recipe being shown.
                    Dim arrRecept As Array = objRs.GetRecordset("SELECT uid, titel, favorit FROM tblRecept WHERE kategori=" & arrKategorier(0, x) & " ORDER BY Titel;")
                    ' The category label shows its name and recipe count. A category named Soppor
                    ' holding four recipes reads "Soppor [4]".
                    .treeViewRecept.Nodes(0).Nodes.Add("1" & arrKategorier(0, x), DoUnEscape(arrKategorier(1, x)) & " [" & arrKategorier(2, x) & "]", 0, 0)
                    For y = 0 To UBound(arrRecept, 2)
                        ' Yields to the message loop for each recipe so the window keeps
                        ' repainting while a large database is listed.
                        Application.DoEvents()
                        If arrRecept(2, y) = True Then
                            If bFirstFav = False Then
                                .treeViewRecept.Nodes(1).Nodes.Add("1" & arrKategorier(0, x), arrKategorier(1, x), 0, 0)
                                iFav = iFav + 1
                                bFirstFav = True
                            End If
                            .treeViewRecept.Nodes(1).Nodes(iFav).Nodes.Add("4" & arrRecept(0, y), DoUnEscape(arrRecept(1, y)), 1, 1)
                        End If
                        ' Compares each row with the remembered uid; the indices of the matching
                        ' row are used by the restore step after EndUpdate.
                        If arrRecept(0, y) = objUserInfo.LastSelectedRecept Then
                            iFound = x
                            jFound = y
                        End If
                        ' Added after the favourites check, so each recipe appears under its
                        ' category whether or not it is also a favourite.
                        .treeViewRecept.Nodes(0).Nodes(x).Nodes.Add("2" & arrRecept(0, y), DoUnEscape(arrRecept(1, y)), 1, 1)
                    Next
                    ' Reset for each category so that the next category's first favourite creates
                    ' its own Favourites node.
                    bFirstFav = False
                Next
            Catch ex As Exception
            End Try
            .treeViewRecept.EndUpdate()

            Select Case objUserInfo.Sprak
                Case enumSprak.Svenska
                    .lblAntalRecept.Text = "Antal recept i din databas: " & objRs.AntalRecept
                Case enumSprak.Engelska
                    .lblAntalRecept.Text = "Number of recipes in your database: " & objRs.AntalRecept
            End Select
            ' LastSelectedKategori is used as an index into the cookbooks root's children, not as
            ' a category uid.
            If objUserInfo.LastSelectedKategori > -1 Then
                Try
                    ' A remembered recipe takes precedence over a remembered category. If the
                    ' recipe was not found, iFound is -1 and Nodes(-1) throws. The Catch then
                    ' disables the recipe buttons, the star boxes and the favourite box.
                    If objUserInfo.LastSelectedRecept > -1 Then
                        .treeViewRecept.SelectedNode = .treeViewRecept.Nodes(0).Nodes(iFound).Nodes(jFound)
                    Else
                        .treeViewRecept.SelectedNode = .treeViewRecept.Nodes(0).Nodes(objUserInfo.LastSelectedKategori)
                        .treeViewRecept.SelectedNode.Expand()
                    End If
                Catch ex As Exception
                    objUserInfo.LastSelectedRootNode = 0
                    .cmdErecept.Enabled = False
                    .cmdSubmitRecipe.Enabled = False
                    .cmdResteRanking.Enabled = False
                    .cmdGetWebRatings.Enabled = False
                    .chkWebRank.Enabled = False
                    .chkFavorite.Enabled = False
                    .picStar1.Enabled = False
                    .picStar2.Enabled = False
                    .picStar3.Enabled = False
                    .picStar4.Enabled = False
                    .picStar5.Enabled = False
                End Try
            Else
                ' With no remembered category, the cookbooks root is selected and opened. The
                ' empty Catch covers a tree with no roots, which happens when Sprak matched
                ' neither language case.
                Try
                    .treeViewRecept.SelectedNode = .treeViewRecept.Nodes(0)
                    .treeViewRecept.SelectedNode.Expand()
                Catch ex As Exception
                End Try
            End If
        End With
    End Sub

    ''' <summary>
    ''' Appends a fourth root for rated recipes with five children labelled 1 to 5 stars. It reaches
    ''' the new root as Nodes(3), so it expects exactly the three roots that ListaKategorier
    ''' creates. The root reuses key "0" and all five children share key "1", so a lookup by key
    ''' returns the first match and only position tells them apart.
    ''' </summary>
    Sub BetygsLista()
        Dim strStar As String = ""

        Select Case objUserInfo.Sprak
            Case enumSprak.Svenska
                ' The Swedish label is plural and the English one singular, so the English
                ' children read "1 Star" through "5 Star".
                strStar = " Stjärnor"
            Case enumSprak.Engelska
                strStar = " Star"
        End Select

        With frmMain
            .treeViewRecept.BeginUpdate()
            Try
                Select Case objUserInfo.Sprak
                    Case enumSprak.Svenska
                        .treeViewRecept.Nodes.Add("0", "Betygsatta recept", 0, 0)
                    Case enumSprak.Engelska
                        .treeViewRecept.Nodes.Add("0", "Rated recipes", 0, 0)
                End Select
                .treeViewRecept.Nodes(3).Nodes.Add("1", "1" & strStar, 0, 0)
                .treeViewRecept.Nodes(3).Nodes.Add("1", "2" & strStar, 0, 0)
                .treeViewRecept.Nodes(3).Nodes.Add("1", "3" & strStar, 0, 0)
                .treeViewRecept.Nodes(3).Nodes.Add("1", "4" & strStar, 0, 0)
                .treeViewRecept.Nodes(3).Nodes.Add("1", "5" & strStar, 0, 0)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            .treeViewRecept.EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Loads recipe uid, fills the HTML template for the current language and shows the result in
    ''' browserRecept. Placeholders such as [recipetitle], [rating] and [servings] are replaced one
    ''' after another. With bMarkSearchWord set, the search words are wrapped in dark red bold. At
    ''' the end the uid is stored as LastSelectedRecept and the star boxes are redrawn, so a caller
    ''' only needs to pass the uid.
    ''' </summary>
    Sub VisaRecept(ByVal uid As Integer, ByVal bMarkSearchWord As Boolean)
        Dim sMessage As String = ""
        Dim iStart As Integer
        Dim iEnd As Integer
        Dim sTemp As String
        Dim y As Integer
        Dim z As Integer
        Dim sTempRating As String
        Dim arrFind() As String
        Dim aa As Integer
        Dim bb As Integer
        Dim cc As Integer

        With frmMain
            ' The module-level arrRecept is replaced before the check. If GetRecept gives no
            ' array, the method leaves without touching the form, and the later IsArray checks in
            ' ReceptRanking, SetReceptRanking and RaderaRecept then skip their work.
            arrRecept = objRs.GetRecept(uid)
            If IsArray(arrRecept) = False Then Exit Sub
            ' In calendar mode the recipe panel is disabled, but the page is still built and
            ' loaded into browserRecept below.
            If .btnShowKalender.Checked = True Then
                iCurrentWindow = 1
                .splitContainerRecept.Panel2.Enabled = False
            Else
                .browserRecept.BringToFront()
                iCurrentWindow = 0
                .splitContainerRecept.Panel2.Enabled = True
                .chkFavorite.Enabled = False
                .chkFavorite.Checked = arrRecept(9, 0)
                .chkFavorite.Enabled = True

                .splitContainerRecept.Panel2.Enabled = True
                .btnDeleteRecipe.Enabled = True
                .btnEditRecipe.Enabled = True
            End If


            ' Cleans the search text the same way TextSearch does. The connectives and the + or -
            ' signs become spaces, and quotes become the codes DoEscape stores, so the words match
            ' stored text. For example "salt and pepper" becomes "salt pepper" and splits into two
            ' words. A connective is only matched with a space on each side.
            sSearchWord = Replace(sSearchWord, "&", " ")
            sSearchWord = Replace(sSearchWord, Chr(34), "&#34;")
            sSearchWord = Replace(sSearchWord, Chr(39), "&#39;")
            sSearchWord = Replace(sSearchWord, " and ", " ")
            sSearchWord = Replace(sSearchWord, " or ", " ")
            sSearchWord = Replace(sSearchWord, " och ", " ")
            sSearchWord = Replace(sSearchWord, " eller ", " ")
            sSearchWord = Replace(sSearchWord, "+", " ")
            sSearchWord = Replace(sSearchWord, "-", " ")
            arrFind = Split(sSearchWord, " ")

            ' Submission is offered only when column 12 is not 1 and column 13 is not 0.
            If arrRecept(12, 0) = 1 Or arrRecept(13, 0) = 0 Then
                .cmdSubmitRecipe.Enabled = False
            Else
                .cmdSubmitRecipe.Enabled = True
            End If

            ' The template is read from disk on every call, so an edited template takes effect on
            ' the next recipe shown.
            Select Case objUserInfo.Sprak
                Case enumSprak.Svenska
                    sMessage = My.Computer.FileSystem.ReadAllText(sUserPath & "\DefaultSe.htm")
                Case enumSprak.Engelska
                    sMessage = My.Computer.FileSystem.ReadAllText(sUserPath & "\Default.htm")
            End Select

            ' The placeholder itself is found case-insensitively. The search words inside the
            ' title are matched with the default case-sensitive comparison.
            If bMarkSearchWord = True Then
                For aa = 0 To UBound(arrFind)
                    sMessage = Replace(sMessage, "[recipetitle]", Replace(arrRecept(1, 0), arrFind(aa), "<font color=" & Chr(34) & "#9d0a0e" & Chr(34) & "><b>" & arrFind(aa) & "</b></font>"), , , vbTextCompare)
                Next
            Else
                sMessage = Replace(sMessage, "[recipetitle]", arrRecept(1, 0))
            End If

            ' Column 11 gives the number of star images to draw. A value of 3 runs y from 0 to 2
            ' and produces three img tags, each followed by a non-breaking space. Zero or less
            ' just clears the placeholder.
            If arrRecept(11, 0) > 0 Then
                sTempRating = ""
                For y = 0 To arrRecept(11, 0) - 1
                    sTempRating = sTempRating & "<img border=" & Chr(34) & "0" & Chr(34) & " src=" & Chr(34) & _
                                  Application.StartupPath & "/star.gif" & Chr(34) & " width=" & Chr(34) & "16" & Chr(34) & " height=" & _
                                  Chr(34) & "16" & Chr(34) & ">&nbsp;"
                Next
                sMessage = Replace(sMessage, "[webrating]", sTempRating)
            Else
                sMessage = Replace(sMessage, "[webrating]", "")
            End If

            ' Same construction for the recipe's own rating from column 6, filling [rating].
            If arrRecept(6, 0) > 0 Then
                sTempRating = ""
                For z = 0 To arrRecept(6, 0) - 1
                    sTempRating = sTempRating & "<img border=" & Chr(34) & "0" & Chr(34) & " src=" & Chr(34) & _
                                  Application.StartupPath & "/star.gif" & Chr(34) & " width=" & Chr(34) & "16" & Chr(34) & " height=" & _
                                  Chr(34) & "16" & Chr(34) & ">&nbsp;"
                Next
                sMessage = Replace(sMessage, "[rating]", sTempRating)
            Else
                sMessage = Replace(sMessage, "[rating]", "")
            End If

            ' Empty servings or time show "N/A"; a time of "00:00" also counts as empty.
            If arrRecept(2, 0).ToString <> "" Then
                sMessage = Replace(sMessage, "[servings]", arrRecept(2, 0))
            Else
                sMessage = Replace(sMessage, "[servings]", "N/A")
            End If

            If arrRecept(3, 0).ToString <> "00:00" And arrRecept(3, 0).ToString <> "" Then
                sMessage = Replace(sMessage, "[time]", arrRecept(3, 0))
            Else
                sMessage = Replace(sMessage, "[time]", "N/A")
            End If

            ' The picture is shown only when images\<uid>.jpg exists. In that case both markers
            ' are dropped and the file path is filled in. Without the file, the whole
            ' [picture]...[/picture] block is cut out.
            If My.Computer.FileSystem.FileExists(sUserPath & "\images\" & arrRecept(0, 0) & ".jpg") Then
                sMessage = Replace(sMessage, "[picture]", "")
                sMessage = Replace(sMessage, "[/picture]", "")
                sMessage = Replace(sMessage, "[picturefile]", sUserPath & "\images\" & arrRecept(0, 0) & ".jpg")
            Else
                ' iEnd adds 10, the length of "[/picture]", so it points just past the closing
                ' marker. With "[picture]" at 100 and "[/picture]" at 150, iEnd is 160 and Mid
                ' takes 60 characters, positions 100 through 159. The template is expected to hold
                ' both markers in this order.
                iStart = InStr(sMessage, "[picture]", CompareMethod.Text)
                iEnd = InStr(sMessage, "[/picture]", CompareMethod.Text) + 10
                sTemp = Mid(sMessage, iStart, iEnd - iStart)
                sMessage = Replace(sMessage, sTemp, "")
            End If

            ' Line breaks are first unified to vbLf and each is then turned into <br>, so text
            ' with CRLF or with bare LF shows separate lines. The highlighting that follows runs
            ' over the whole page built so far, ignoring case, not only over the ingredients.
            If arrRecept(4, 0).ToString <> "" Then
                sMessage = Replace(sMessage, "[ingredients]", Replace(Replace(arrRecept(4, 0), vbNewLine, vbLf), vbLf, "<br>"))

                If bMarkSearchWord = True Then
                    For bb = 0 To UBound(arrFind)
                        sMessage = Replace(sMessage, arrFind(bb), "<font color=" & Chr(34) & "#9d0a0e" & Chr(34) & "><b>" & arrFind(bb) & "</b></font>", , , vbTextCompare)
                    Next
                End If
            Else
                sMessage = Replace(sMessage, "[ingredients]", "")
            End If

            If arrRecept(5, 0).ToString <> "" Then
                sMessage = Replace(sMessage, "[instructions]", Replace(Replace(arrRecept(5, 0), vbNewLine, vbLf), vbLf, "<br>"))

                If bMarkSearchWord = True Then
                    For cc = 0 To UBound(arrFind)
                        sMessage = Replace(sMessage, arrFind(cc), "<font color=" & Chr(34) & "#9d0a0e" & Chr(34) & "><b>" & arrFind(cc) & "</b></font>", , , vbTextCompare)
                    Next
                End If
            Else
                sMessage = Replace(sMessage, "[instructions]", "")
            End If

            ' The author block depends on which of e-mail (column 14) and name (column 16) are
            ' present. Both give a mailto link labelled with the name. A name alone goes as plain
            ' text into [author]. An e-mail alone gives a link labelled with the address. Neither
            ' clears both placeholders. Whichever placeholder is not used is emptied.
            If arrRecept(14, 0).ToString <> "" And arrRecept(16, 0).ToString <> "" Then
                Select Case objUserInfo.Sprak
                    Case enumSprak.Engelska
                        sMessage = Replace(sMessage, "[email]", "Submited by: <a href=mailto:" & Chr(34) & arrRecept(14, 0) & Chr(34) & ">" & arrRecept(16, 0) & "</a>")
                    Case enumSprak.Svenska
                        sMessage = Replace(sMessage, "[email]", "Inskickat av: <a href=mailto:" & Chr(34) & arrRecept(14, 0) & Chr(34) & ">" & arrRecept(16, 0) & "</a>")
                End Select
                sMessage = Replace(sMessage, "[author]", "")

            Else
                If arrRecept(14, 0).ToString = "" And arrRecept(16, 0).ToString <> "" Then
                    sMessage = Replace(sMessage, "[email]", "")
                    sMessage = Replace(sMessage, "[author]", arrRecept(16, 0))
                Else
                    If arrRecept(14, 0).ToString <> "" And arrRecept(16, 0).ToString = "" Then
                        sMessage = Replace(sMessage, "[email]", "<a href=mailto:" & Chr(34) & arrRecept(14, 0) & Chr(34) & ">" & arrRecept(14, 0) & "</a>")
                        sMessage = Replace(sMessage, "[author]", "")
                    Else
                        If arrRecept(14, 0).ToString = "" And arrRecept(16, 0).ToString = "" Then
                            sMessage = Replace(sMessage, "[email]", "")
                            sMessage = Replace(sMessage, "[author]", "")
                        End If
                    End If
                End If
            End If

            ' The homepage link opens in a window targeted "_new", keeping the recipe page in
            ' place.
            If arrRecept(15, 0).ToString <> "" Then
                sMessage = Replace(sMessage, "[homepage]", "<a href=" & Chr(34) & arrRecept(15, 0) & Chr(34) & " target=" & _
                                   Chr(34) & "_new" & Chr(34) & ">" & arrRecept(15, 0) & "</a>")
            Else
                sMessage = Replace(sMessage, "[homepage]", "")
            End If

            ' The uid is recorded only after the page has been handed over, so an exception
            ' earlier leaves the previous LastSelectedRecept in place.
            .browserRecept.DocumentText = sMessage
            objUserInfo.LastSelectedRecept = arrRecept(0, 0)

            ReceptRanking()
        End With
    End Sub


    ''' <summary>
    ''' Shows column 6 as five picture boxes filled from the left. A rating of 3 puts star.gif in
    ''' boxes 1 to 3 and zerostar.gif in boxes 4 and 5. Any value outside 0 to 5 shows all five
    ''' empty. With no recipe loaded, the boxes are left as they are.
    ''' </summary>
    Sub ReceptRanking()
        With frmMain
            If IsArray(arrRecept) Then
                Select Case arrRecept(6, 0)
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
            End If
        End With
    End Sub


    ''' <summary>
    ''' Saves rating iRank for recipe uid and mirrors it into arrRecept. When the user allows
    ''' submitting ratings and column 7 is 0, it also marks the row as submitted. It then sends the
    ''' rating, the recipe's column 8 value and the language to the web service through
    ''' browserUpdater.
    ''' </summary>
    Sub SetReceptRanking(ByVal uid As Integer, ByVal iRank As Integer)
        With frmMain
            If IsArray(arrRecept) Then
                objRs.UpdateRecordset("UPDATE tblRecept SET rating=" & iRank & " WHERE uid=" & uid & ";")
                arrRecept(6, 0) = iRank

                If objUserInfo.SubmitRating = 1 And arrRecept(7, 0) = 0 Then
                    Select Case objUserInfo.Sprak
                        Case enumSprak.Svenska
                            .lblStatus.Text = "Skickar betyg till velvelix.example..."
                        Case enumSprak.Engelska
                            .lblStatus.Text = "Submiting rating to velvelix.example..."
                    End Select
                    iWebUpdaterStatus = 1
                    ' ratingsubmited is written to the database before the request starts, not
                    ' after it answers.
                    objRs.UpdateRecordset("UPDATE tblRecept SET rating=" & iRank & ", ratingsubmited=1 WHERE uid=" & uid & ";")
                    .browserUpdater.Navigate("http://www.velvelix.example/cookbook/_subs/setreciperating.asp?uid=" & arrRecept(8, 0) & "&rating=" & iRank & "&lang=" & objUserInfo.Sprak)
                End If
                ' ReceptRanking redraws from the updated arrRecept. VisaRecept then reloads the
                ' row from the database with highlighting off.
                ReceptRanking()

                VisaRecept(arrRecept(0, 0), False)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deletes each recipe checked in the search tree, after one confirmation. Search nodes use the
    ''' same key forms as treeViewRecept ("1" + category uid, "2" + recipe uid), so each deletion
    ''' can also find and remove the matching cookbook and favourite nodes. For each recipe, the
    ''' rows in tblRecept and tblMatsedel go first, then the tree nodes.
    ''' </summary>
    Sub RaderaReceptSearch()
        Dim sMessage As String = ""
        Dim sTitle As String = ""
        Dim i As Integer
        Dim p As Integer
        Dim t As TreeNode
        Dim u As Integer
        Dim w As Integer
        Dim iCount As Integer

        With frmMain
            ' The first pass only counts the checked recipe nodes, two levels below the search
            ' root, so the prompt can state the number.
            If .treeViewSearch.Nodes.Count > 0 Then
                For w = 0 To .treeViewSearch.Nodes(0).Nodes.Count - 1
                    For u = 0 To .treeViewSearch.Nodes(0).Nodes(w).Nodes.Count - 1
                        If .treeViewSearch.Nodes(0).Nodes(w).Nodes(u).Checked = True Then
                            iCount = iCount + 1
                        End If
                    Next
                Next
            End If
            If iCount > 0 Then

                Select Case objUserInfo.Sprak
                    Case enumSprak.Svenska
                        sMessage = "Vill du verkligen radera alla markerade recept?" & vbCrLf & iCount & " recept kommer att raderas."
                        sTitle = "Radera recept"
                    Case enumSprak.Engelska
                        sMessage = "Do you really want to delete all the selected recipes?" & vbCrLf & iCount & " will be deleted."
                        sTitle = "Delete recipes"
                End Select
                ' DefaultButton2 makes No the default answer, so pressing Enter deletes nothing.
                If MsgBox(sMessage, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.YesNo, sTitle) = MsgBoxResult.Yes Then
                    .treeViewSearch.BeginUpdate()
                    ' For Each walks the category nodes while i tracks the same position for
                    ' indexed access. Only recipe nodes beneath them are removed, so the
                    ' collection being enumerated does not change.
                    For Each t In .treeViewSearch.Nodes(0).Nodes
                        ' The upper bound is fixed when the loop starts, while removals shrink the
                        ' list. The p < Count check skips the leftover passes, and p - 1 revisits
                        ' the index the next node has moved into. With A, B, C where A and B are
                        ' checked: A goes and p is 0 again; B goes and p is 0 again; C stays;
                        ' passes 1 and 2 are skipped.
                        For p = 0 To .treeViewSearch.Nodes(0).Nodes(i).Nodes.Count - 1
                            If p < .treeViewSearch.Nodes(0).Nodes(i).Nodes.Count Then
                                If .treeViewSearch.Nodes(0).Nodes(i).Nodes(p).Checked = True Then
                                    'Check whether to delete from favorites or not
                                    If objRs.IsFavorit(Mid(.treeViewSearch.Nodes(0).Nodes(i).Nodes(p).Name, 2)) = True Then
                                        ' The favourite node key is rebuilt by swapping the "2"
                                        ' prefix for "4". The search category node's key already
                                        ' has the same form as the Favourites category key.
                                        RaderaFavorit(.treeViewSearch.Nodes(0).Nodes(i).Name, "4" & Mid(.treeViewSearch.Nodes(0).Nodes(i).Nodes(p).Name, 2))
                                    End If
                                    objRs.UpdateRecordset("DELETE FROM tblRecept WHERE uid=" & Mid(.treeViewSearch.Nodes(0).Nodes(i).Nodes(p).Name, 2) & ";")
                                    objRs.UpdateRecordset("DELETE FROM tblMatsedel WHERE recept=" & Mid(.treeViewSearch.Nodes(0).Nodes(i).Nodes(p).Name, 2) & ";")
                                    ' Removes the same recipe from the cookbook tree by key:
                                    ' category "1" + uid, then recipe "2" + uid.
                                    .treeViewRecept.Nodes(0).Nodes("1" & Mid(.treeViewSearch.Nodes(0).Nodes(i).Name, 2)).Nodes("2" & Mid(.treeViewSearch.Nodes(0).Nodes(i).Nodes(p).Name, 2)).Remove()
                                    .treeViewSearch.Nodes(0).Nodes(i).Nodes(p).Remove()

                                    p = p - 1
                                End If
                            End If
                        Next
                        i = i + 1
                    Next
                    .treeViewSearch.EndUpdate()
                    .treeViewSearch.Refresh()
                    Select Case objUserInfo.Sprak
                        Case enumSprak.Svenska
                            .lblAntalRecept.Text = "Antal recept i din databas: " & objRs.AntalRecept
                        Case enumSprak.Engelska
                            .lblAntalRecept.Text = "Number of recipes in your database: " & objRs.AntalRecept
                    End Select
                End If
            End If
        End With

    End Sub


    ''' <summary>
    ''' Takes a recipe's node out of Favorites, where it sits under its category's node, and that
    ''' node too once it is empty.
    ''' </summary>
    Sub RaderaFavorit(ByVal sKategoriKey As String, ByVal sReceptKey As String)
        ' Nodes(1) is the Favourites root as built by ListaKategorier.
        With frmMain.treeViewRecept.Nodes(1).Nodes
            ' The key indexer returns Nothing for an unknown key, so this check stops a category
            ' without favourites from causing a null access. RemoveByKey with a missing recipe key
            ' leaves the collection unchanged.
            If .ContainsKey(sKategoriKey) Then
                .Item(sKategoriKey).Nodes.RemoveByKey(sReceptKey)
                If .Item(sKategoriKey).Nodes.Count = 0 Then .RemoveByKey(sKategoriKey)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deletes the recipe being shown, after confirmation, and then brings the trees in line. The
    ''' category label gets its new count, or the category node goes once it is empty. The favourite
    ''' node goes, the selected search node goes when the search tab is showing, and the latest list
    ''' is rebuilt.
    ''' </summary>
    Sub RaderaRecept()
        Dim sMessage As String = ""
        Dim sTitle As String = ""
        Dim arrDel(2) As Object
        Dim arrKategori As Array

        With frmMain
            If IsArray(arrRecept) Then
                Select Case objUserInfo.Sprak
                    Case enumSprak.Svenska
                        sMessage = "Är du säker på att du vill radera receptet " & arrRecept(1, 0) & "?"
                        sTitle = "Radera recept"
                    Case enumSprak.Engelska
                        sMessage = "Are you sure you want to delete recipe " & arrRecept(1, 0) & "?"
                        sTitle = "Delete recipe"
                End Select

                If MsgBox(sMessage, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.YesNo, sTitle) = MsgBoxResult.Yes Then
                    ' Copied before the deletions so that the node keys can still be built from
                    ' uid and category afterwards.
                    arrDel(0) = arrRecept(0, 0)
                    arrDel(1) = arrRecept(9, 0)
                    arrDel(2) = arrRecept(10, 0)

                    objRs.UpdateRecordset("DELETE FROM tblRecept WHERE uid=" & arrDel(0) & ";")
                    objRs.UpdateRecordset("DELETE FROM tblMatsedel WHERE recept=" & arrDel(0) & ";")
                    ' Counts the recipes left in the old category after the row is gone. An empty
                    ' category gives no rows, IsArray fails, and the Else branch removes its node.
                    ' For example, a label ending "[3]" becomes "[2]".
                    arrKategori = objRs.GetRecordset("SELECT tblKategorier.kategori, Count(tblRecept.kategori) AS CountOfKategori FROM tblKategorier INNER JOIN tblRecept ON tblKategorier.uid = tblRecept.kategori GROUP BY tblKategorier.uid, tblKategorier.kategori HAVING(((tblKategorier.uid) = " & arrRecept(10, 0) & ") And ((Count(tblRecept.kategori)) > 0));")
                    If IsArray(arrKategori) Then
                        ' IndexOfKey finds the category node by key "1" + category uid, and its
                        ' label is rebuilt from the name and the remaining count.
                        .treeViewRecept.Nodes(0).Nodes(.treeViewRecept.Nodes(0).Nodes.IndexOfKey("1" & arrDel(2))).Text = arrKategori(0, 0) & " [" & arrKategori(1, 0) & "]"
                        .treeViewRecept.Nodes(0).Nodes.Item("1" & arrDel(2)).Nodes("2" & arrDel(0)).Remove()
                    Else
                        .treeViewRecept.Nodes(0).Nodes(.treeViewRecept.Nodes(0).Nodes.IndexOfKey("1" & arrDel(2))).Remove()
                    End If
                    ' The tree is asked, not arrRecept: the favourite box may have changed since it was read.
                    RaderaFavorit("1" & arrDel(2), "4" & arrDel(0))

                    ' On the search tab (index 1), the selected search node is taken to be the
                    ' deleted recipe and is removed.
                    If .tabTree.SelectedIndex = 1 Then
                        .treeViewSearch.SelectedNode.Remove()
                    End If

                    Select Case objUserInfo.Sprak
                        Case enumSprak.Svenska
                            .lblAntalRecept.Text = "Antal recept i din databas: " & objRs.AntalRecept
                        Case enumSprak.Engelska
                            .lblAntalRecept.Text = "Number of recipes in your database: " & objRs.AntalRecept
                    End Select

                    .treeViewRecept.BeginUpdate()
                    ' SenasteRecepten makes its own BeginUpdate/EndUpdate calls inside this pair.
                    ' The tree counts nested calls, so it redraws once the outer EndUpdate runs.
                    SenasteRecepten(objUserInfo.NrLatestRecipes)
                    .treeViewRecept.EndUpdate()
                End If
            End If
        End With
    End Sub


    'Converts encoded string to normal string
    Public Function DoUnEscape(ByVal sText As String) As String
        ' Reverses DoEscape and also turns <br> back into line breaks, so "Tom&#39;s &#60;b&#62;"
        ' becomes "Tom's <b>". Len of Nothing is 0, so Nothing comes back as an empty string.
        If Len(sText) > 0 Then
            sText = Replace(sText, "&#39;", "'")
            sText = Replace(sText, "&#34;", Chr(34))
            sText = Replace(sText, "&#60;", "<")
            sText = Replace(sText, "&#62;", ">")
            sText = Replace(sText, "<br>", vbNewLine)

            Return sText
        Else
            Return ""
        End If
    End Function

    'Converts special characters to HTML character codes to be used as a string in an SQL-statement
    Public Function DoEscape(ByVal sText As String) As String
        ' Each of the four characters maps to a numeric entity, so "Tom's <b>" becomes "Tom&#39;s
        ' &#60;b&#62;". The ampersand itself is left as it is.
        sText = Replace(sText, "'", "&#39;")
        sText = Replace(sText, Chr(34), "&#34;")
        sText = Replace(sText, "<", "&#60;")
        sText = Replace(sText, ">", "&#62;")

        Return sText
    End Function

    'Doubles single quotes so the text can be placed inside a quoted SQL string
    Private Function SqlText(ByVal sText As String) As String
        ' For example, "Tom's" becomes "Tom''s", which the database reads back as Tom's.
        Return Replace(sText, "'", "''")
    End Function


    ''' <summary>
    ''' Deletes category iUid and its recipes after confirmation, removing the recipe rows before
    ''' the category row. The tree's selected node is then removed, so the category node is expected
    ''' to be the one selected.
    ''' </summary>
    Sub RaderaKategori(ByVal iUid As Integer)
        Dim sMessage As String = ""
        Dim sTitle As String = ""

        With frmMain
            Select Case objUserInfo.Sprak
                Case enumSprak.Svenska
                    sMessage = "Vill du verkligen radera denna kategori och alla dess recept?"
                    sTitle = "Radera kategori"
                Case enumSprak.Engelska
                    sMessage = "Do you realy want to delete this category and all it's recipes?"
                    sTitle = "Delete category"
            End Select

            If MsgBox(sMessage, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.YesNo, _
                      sTitle) = MsgBoxResult.Yes Then
                objRs.UpdateRecordset("DELETE FROM tblRecept WHERE kategori=" & iUid & ";")
                objRs.UpdateRecordset("DELETE FROM tblKategorier WHERE uid=" & iUid & ";")
                .treeViewRecept.SelectedNode.Remove()

                Select Case objUserInfo.Sprak
                    Case enumSprak.Svenska
                        .lblAntalRecept.Text = "Antal recept i din databas: " & objRs.AntalRecept
                    Case enumSprak.Engelska
                        .lblAntalRecept.Text = "Number of recipes in your database: " & objRs.AntalRecept
                End Select

            End If
        End With
    End Sub

    ''' <summary>
    ''' Parses a web service answer given in tmpText. The first line must be exactly "Success", and
    ''' each line after it holds comma-separated fields. For each line whose third field is above 0,
    ''' the second field divided by the third is stored as webrating for the recipe whose webuid is
    ''' the first field. The shown recipe is then redrawn with the new values.
    ''' </summary>
    Sub GetWebRatings(ByVal tmpText As String)
        Dim arrRating As Array
        Dim arrFindStart As Array
        Dim x As Integer

        With frmMain
            arrFindStart = Split(tmpText, vbNewLine, , CompareMethod.Binary)
            Try
                If arrFindStart(0) = "Success" Then
                    ' The loop stops at UBound - 1, so the piece after the final line break is
                    ' never parsed. For the answer "Success", "57,14,4", "" only the middle line
                    ' is used.
                    For x = 1 To UBound(arrFindStart, 1) - 1
                        arrRating = Split(arrFindStart(x), ",")
                        If arrRating(2) > 0 Then
                            ' Convert.ToInt16 rounds halves to even: 14 / 4 = 3.5 gives 4, 10 / 4
                            ' = 2.5 gives 2, and 13 / 4 = 3.25 gives 3. The text fields are
                            ' converted implicitly for the comparison and the division.
                            objRs.UpdateRecordset("UPDATE tblRecept SET webrating=" & Convert.ToInt16(arrRating(1) / arrRating(2)) & " WHERE webuid=" & Val(arrRating(0)) & ";")
                        End If

                    Next
                    Select Case objUserInfo.Sprak
                        Case enumSprak.Svenska
                            .lblStatus.Text = "Betygen har laddats ner."
                        Case enumSprak.Engelska
                            .lblStatus.Text = "Webratings downloaded successfully."
                    End Select
                    .tmrStatusBar.Enabled = True

                    If IsArray(arrRecept) Then
                        VisaRecept(arrRecept(0, 0), False)
                    End If
                Else
                    ' An answer not starting with "Success" is shown whole in the status bar.
                    .lblStatus.Text = tmpText
                    .tmrStatusBar.Enabled = True
                End If
            Catch ex As Exception
                ' An exception, for example from a line with fewer than three fields, ends
                ' parsing. Updates already written stay, and the status timer still starts.
                .tmrStatusBar.Enabled = True
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Fills submit.htm with the shown recipe, the user's mail address and the language, each value
    ''' prefixed "#scs#", and loads the result into browserUpdater. Expects arrRecept to hold a
    ''' recipe.
    ''' </summary>
    Sub SubmitRecept()
        Dim sMessage As String = My.Computer.FileSystem.ReadAllText(sUserPath & "\submit.htm")

        With frmMain
            sMessage = Replace(sMessage, "[titel]", "#scs#" & arrRecept(1, 0))
            sMessage = Replace(sMessage, "[kategori]", "#scs#" & arrRecept(10, 0))
            sMessage = Replace(sMessage, "[portioner]", "#scs#" & arrRecept(2, 0))
            sMessage = Replace(sMessage, "[tid]", "#scs#" & arrRecept(3, 0))
            sMessage = Replace(sMessage, "[ingredienser]", "#scs#" & arrRecept(4, 0))
            sMessage = Replace(sMessage, "[anvisningar]", "#scs#" & arrRecept(5, 0))
            sMessage = Replace(sMessage, "[rating]", "#scs#" & arrRecept(6, 0))
            sMessage = Replace(sMessage, "[epost]", "#scs#" & arrRecept(14, 0))
            sMessage = Replace(sMessage, "[hemsida]", "#scs#" & arrRecept(15, 0))
            sMessage = Replace(sMessage, "[anvnamn]", "#scs#" & arrRecept(16, 0))
            ' GetKategoriNamn is passed the recipe uid from column 0, not the category uid in
            ' column 10.
            sMessage = Replace(sMessage, "[kategorinamn]", "#scs#" & objRs.GetKategoriNamn(arrRecept(0, 0)))

            sMessage = Replace(sMessage, "[anvmail]", "#scs#" & objUserInfo.AnvMail)
            sMessage = Replace(sMessage, "[lang]", "#scs#" & objUserInfo.Sprak)

            ' Status 3 is set before the page is handed to browserUpdater.
            iWebUpdaterStatus = 3
            Select Case objUserInfo.Sprak
                Case enumSprak.Svenska
                    .lblStatus.Text = "Skickar recept " & arrRecept(1, 0) & "..."
                Case enumSprak.Engelska
                    .lblStatus.Text = "Submitting recipe " & arrRecept(1, 0) & "..."
            End Select

            .browserUpdater.DocumentText = sMessage
        End With
    End Sub


    ''' <summary>
    ''' Imports recipes from the page held in browserUpdater. Each record ends with
    ''' "&lt;/recept&gt;" and holds up to 13 fields between "&lt;#" and "#&gt;", in a fixed order.
    ''' Records whose webuid is already stored are skipped. Each new record gets its category looked
    ''' up by name, or created, and is then inserted. Afterwards the newest recipe becomes the
    ''' remembered one, and the tree and latest list are rebuilt.
    ''' </summary>
    Sub DownloadRecept()
        Dim arrKategori As Array
        Dim arrSenaste As Array
        Dim arrData(12) As String
        Dim x As Integer
        Dim i As Integer
        Dim iTidRating As Integer
        Dim sTempText As String = ""
        Dim sHTMLText As String
        Dim arrSplit() As String
        Dim iStart As Integer
        Dim iCount As Integer = 0
        Dim arrCheck As Array

        With frmMain
            sHTMLText = .browserUpdater.DocumentText
            arrSplit = Split(sHTMLText, "</recept>")
            ' UBound - 1 drops the text after the last "</recept>", which holds no record.
            For x = 0 To UBound(arrSplit) - 1
                ' Each pass takes the first remaining "<#...#>" pair and then cuts the record just
                ' after its "#>", so field i comes from the i-th marker pair.
                For i = 0 To 12
                    iStart = InStr(arrSplit(x), "<#", CompareMethod.Text)
                    If iStart > 0 Then
                        iStart = iStart + 2
                        ' Stored escaped, as the program stores its own recipes, so that the
                        ' recipe page shows it as text.
                        arrData(i) = DoEscape(Mid(arrSplit(x), iStart, InStr(arrSplit(x), "#>", CompareMethod.Text) - iStart))
                        sTempText = sTempText & arrData(i) & vbNewLine
                        arrSplit(x) = Mid(arrSplit(x), InStr(arrSplit(x), "#>", CompareMethod.Text) + 2)
                        iStart = 0
                    End If
                Next
                ' The rating is field 7 divided by field 8. Assigning the Double to an Integer
                ' rounds it, so "14" and "4" give 3.5 and then 4. Either field being "0" gives 0,
                ' which avoids a division by zero.
                If arrData(7) <> "0" And arrData(8) <> "0" Then
                    iTidRating = arrData(7) / arrData(8)
                Else
                    iTidRating = 0
                End If
                ' webuid identifies a downloaded recipe; a record already stored under it is
                ' neither inserted nor counted.
                arrCheck = objRs.GetRecordset("SELECT uid FROM tblRecept WHERE webuid=" & Val(arrData(0)) & ";")
                If Not IsArray(arrCheck) Then
                    ' The category is matched by the name in field 12, in the escaped form it is
                    ' stored in.
                    arrKategori = objRs.GetRecordset("SELECT uid FROM tblKategorier WHERE kategori='" & SqlText(arrData(12)) & "';")
                    If IsArray(arrKategori) Then
                        arrData(2) = arrKategori(0, 0)
                    Else
                        ' The new category stores field 2, which still holds the downloaded id at
                        ' this point, as its webuid. Its local uid is then read as the highest uid
                        ' in tblKategorier and overwrites field 2.
                        objRs.UpdateRecordset("INSERT INTO tblKategorier (webuid, kategori) VALUES (" & Val(arrData(2)) & ", '" & SqlText(arrData(12)) & "');")
                        arrSenaste = objRs.GetRecordset("SELECT TOP 1 uid FROM tblKategorier ORDER BY uid DESC;")
                        arrData(2) = arrSenaste(0, 0)
                    End If

                    ' Values by position: field 0 webuid, 1 title, 2 local category uid, 3
                    ' servings, 4 time, 5 ingredients, 6 instructions, then the computed rating, 9
                    ' e-mail, 10 name, 11 homepage. Numbers pass through Val, which gives 0 for
                    ' text that does not start with a number.
                    objRs.UpdateRecordset("INSERT INTO tblRecept (webuid, titel, kategori, portioner, tid, ingredienser, anvisningar, rating, epost, anvnamn, hemsida) VALUES (" & _
                                        Val(arrData(0)) & ", '" & _
                                        SqlText(arrData(1)) & "', " & _
                                        Val(arrData(2)) & ", '" & _
                                        SqlText(arrData(3)) & "', '" & _
                                        SqlText(arrData(4)) & "', '" & _
                                        SqlText(arrData(5)) & "', '" & _
                                        SqlText(arrData(6)) & "', '" & _
                                        iTidRating & "', '" & _
                                        SqlText(arrData(9)) & "', '" & _
                                        SqlText(arrData(10)) & "', '" & _
                                        SqlText(arrData(11)) & "');")
                    iCount = iCount + 1
                End If
                iTidRating = 0
            Next
            ' The highest uid is taken as the newest recipe whether or not anything was inserted.
            ' ListaKategorier below uses it when it restores the selection.
            arrSenaste = objRs.GetRecordset("SELECT TOP 1 uid FROM tblRecept ORDER BY uid DESC;")
            objUserInfo.LastSelectedRecept = arrSenaste(0, 0)
            If iCount = 0 Then
                Select Case objUserInfo.Sprak
                    Case enumSprak.Svenska
                        .lblStatus.Text = "Inga nya recept..."
                    Case enumSprak.Engelska
                        .lblStatus.Text = "No new recipes..."
                End Select
            Else
                Select Case objUserInfo.Sprak
                    Case enumSprak.Svenska
                        .lblStatus.Text = iCount & " recept nerladdade..."
                    Case enumSprak.Engelska
                        .lblStatus.Text = iCount & " recipe(s) downloaded successfully..."
                End Select
            End If
            objUserInfo.LastReceptUpdate = objRs.GetMaxUid
            .tmrStatusBar.Enabled = True
            ListaKategorier()
            SenasteRecepten(objUserInfo.NrLatestRecipes)
            .cmdDownloadRecipes.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Downloads the update named by sVersion into the program folder, then starts updater.exe from
    ''' there and closes the main form. A failure in the download or in starting the updater is
    ''' shown in the status bar, and the form stays open.
    ''' </summary>
    Sub DownloadUpdate(ByVal sVersion As String)
        With frmMain
            Dim WebClient As New WebClient
            .lblStatus.Text = "Downloading update..."
            Try
                ' DownloadFile blocks until it finishes, so the message loop runs once first to
                ' paint the status text.
                Application.DoEvents()
                WebClient.DownloadFile("http://www.velvelix.example/cookbook/updates/scs" & sVersion & ".exe", Application.StartupPath & "\scs" & sVersion & ".exe")
                .lblStatus.Text = "Download completed..."
                .tmrStatusBar.Enabled = True

                Shell(Application.StartupPath & "\updater.exe", AppWinStyle.NormalFocus)
                .Close()
            Catch ex As Exception
                .lblStatus.Text = ex.Message
                .tmrStatusBar.Enabled = True
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Replaces the children of the latest-recipes root, Nodes(2), with the iAntal newest recipes
    ''' by uid. They use key "2" + uid, the same form as recipes under the cookbooks root.
    ''' </summary>
    Sub SenasteRecepten(ByVal iAntal As Integer)
        Dim arrTemp As Array
        Dim x As Integer
        Dim i As Integer

        With frmMain
            arrTemp = objRs.GetRecordset("SELECT TOP " & iAntal & " uid, titel, kategori FROM tblRecept ORDER BY uid DESC;")
            Try
                .treeViewRecept.BeginUpdate()
                ' The count is read once when the loop starts, and index 0 is removed that many
                ' times, which empties the list whatever its length.
                For x = 0 To .treeViewRecept.Nodes(2).Nodes.Count - 1
                    .treeViewRecept.Nodes(2).Nodes(0).Remove()
                Next

                ' With no rows the result is not an array and UBound throws. The Catch still calls
                ' EndUpdate so that the update calls stay paired, and the list stays empty.
                For i = 0 To UBound(arrTemp, 2)
                    Application.DoEvents()
                    .treeViewRecept.Nodes(2).Nodes.Add("2" & arrTemp(0, i), DoUnEscape(arrTemp(1, i)), 1, 1)
                Next
                .treeViewRecept.EndUpdate()
            Catch ex As Exception
                .treeViewRecept.EndUpdate()
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Searches titles, ingredients and instructions for each word of three or more letters,
    ''' optionally with a minimum rating. Hits are listed in treeViewSearch grouped by category,
    ''' with the key forms ("1" + category uid, "2" + recipe uid) that RaderaReceptSearch relies on.
    ''' The search tab is then brought to the front.
    ''' </summary>
    Sub TextSearch(ByVal tmpText As String)
        Dim arrSearch() As String
        Dim x As Integer
        Dim sQuery As String = ""
        Dim sTempQuery As String = ""
        Dim arrSearchRecipes As Array
        Dim iNodeCount As Integer
        Dim sFinish As String = ""
        Dim sTempRating As String = ""
        Dim i As Integer

        With frmMain
            ' The text box decides whether words are searched at all, while the words themselves
            ' come from tmpText.
            If .txtSearchRecipes.Text <> "" Then
                ' Same cleaning as in VisaRecept, so the highlighted words are the ones that were
                ' searched for.
                tmpText = Replace(tmpText, " and ", " ")
                tmpText = Replace(tmpText, " or ", " ")
                tmpText = Replace(tmpText, " och ", " ")
                tmpText = Replace(tmpText, " eller ", " ")
                tmpText = Replace(tmpText, "+", " ")
                tmpText = Replace(tmpText, "-", " ")
                tmpText = Replace(tmpText, "&", " ")
                tmpText = Replace(tmpText, Chr(34), "&#34;")
                tmpText = Replace(tmpText, Chr(39), "&#39;")
                arrSearch = Split(tmpText, " ")

                ' Each word adds a group that matches if the word occurs in any of the three
                ' columns. Groups are joined with AND, so each word must occur somewhere. "salt
                ' pepper" gives two groups, and the final " AND ", five characters long, is cut
                ' off.
                For x = 0 To UBound(arrSearch)
                    If Len(arrSearch(x)) >= 3 Then
                        sTempQuery = sTempQuery & "((((tblRecept.titel) Like '%" & arrSearch(x) & "%')) OR (((tblRecept.ingredienser) Like '%" & _
                                     arrSearch(x) & "%')) OR (((tblRecept.anvisningar) Like '%" & arrSearch(x) & "%'))) AND "
                    End If
                Next
                If Len(sTempQuery) >= 5 Then
                    sTempQuery = Mid(sTempQuery, 1, Len(sTempQuery) - 5)
                Else
                    ' Words under three letters are not searched for, so a text of only such words
                    ' searches for nothing.
                    Exit Sub
                End If

                ' The rating label's text picks the column to filter on. The combo box index is
                ' the minimum, so index 3 keeps recipes rated 3 or higher; index 0 means no rating
                ' filter.
                Select Case .lblBetyg.Text
                    Case "recept med betyg", "recipes rated"
                        sTempRating = "tblRecept.rating"
                    Case "recept med webbetyg", "recipes webrated"
                        sTempRating = "tblRecept.webrating"
                End Select

                If .cmbRating.SelectedIndex > 0 Then
                    sTempQuery = sTempQuery & " AND " & sTempRating & ">=" & .cmbRating.SelectedIndex
                End If
            ' Without search text, the rating alone forms the condition, so the column is named
            ' without its table.
            ElseIf .cmbRating.SelectedIndex > 0 Then
                Select Case .lblBetyg.Text
                    Case "recept med betyg", "recipes rated"
                        sTempRating = "rating"
                    Case "recept med webbetyg", "recipes webrated"
                        sTempRating = "webrating"
                End Select

                If .cmbRating.SelectedIndex > 0 Then
                    sTempQuery = sTempRating & ">=" & .cmbRating.SelectedIndex
                End If
            End If

            ' Rows come back sorted by category name, then title. Columns read below: 0 recipe
            ' uid, 1 category name, 2 title, 7 category uid.
            sQuery = "SELECT tblRecept.uid, tblKategorier.kategori, tblRecept.titel, tblRecept.ingredienser, tblRecept.anvisningar, tblRecept.rating, " & _
                     "tblRecept.webrating, tblKategorier.uid " & _
                     "FROM tblRecept INNER JOIN tblKategorier ON tblRecept.kategori = tblKategorier.uid " & _
                     "WHERE " & sTempQuery & " ORDER BY tblKategorier.kategori, tblRecept.titel;"

            arrSearchRecipes = objRs.GetRecordset(sQuery)

            .treeViewSearch.BeginUpdate()
            .treeViewSearch.Nodes.Clear()
            Select Case objUserInfo.Sprak
                Case enumSprak.Svenska
                    .treeViewSearch.Nodes.Add("0", "Sökresultat", 0, 0)
                Case enumSprak.Engelska
                    .treeViewSearch.Nodes.Add("0", "Searchresult", 0, 0)
            End Select
            If IsArray(arrSearchRecipes) Then
                Try
                    For i = 0 To UBound(arrSearchRecipes, 2)
                        ' Because rows arrive grouped by category, a new category node is added
                        ' whenever the name differs from the previous row. iNodeCount - 1 is then
                        ' the index of the node just added.
                        If sFinish <> arrSearchRecipes(1, i) Then
                            Application.DoEvents()
                            .treeViewSearch.Nodes(0).Nodes.Add("1" & arrSearchRecipes(7, i), DoUnEscape(arrSearchRecipes(1, i)), 0, 0)
                            iNodeCount = iNodeCount + 1
                        End If
                        Application.DoEvents()
                        .treeViewSearch.Nodes(0).Nodes(iNodeCount - 1).Nodes.Add("2" & arrSearchRecipes(0, i), DoUnEscape(arrSearchRecipes(2, i)), 1, 1)
                        sFinish = arrSearchRecipes(1, i)
                    Next
                Catch ex As Exception
                End Try

                Select Case objUserInfo.Sprak
                    Case enumSprak.Svenska
                        ' UBound of the second dimension plus one gives the number of rows found.
                        .lblSearchResult.Text = "Hittade " & UBound(arrSearchRecipes, 2) + 1 & " recept"
                    Case enumSprak.Engelska
                        .lblSearchResult.Text = "Found " & UBound(arrSearchRecipes, 2) + 1 & " recipes"
                End Select
            Else
                Select Case objUserInfo.Sprak
                    Case enumSprak.Svenska
                        .lblSearchResult.Text = "Hittade 0 recept"
                    Case enumSprak.Engelska
                        .lblSearchResult.Text = "Found 0 recipes"
                End Select
            End If
            .treeViewSearch.EndUpdate()
            .tabTree.SelectTab(1)
            .treeViewSearch.Nodes(0).Expand()
        End With
    End Sub

    ''' <summary>
    ''' Shows a status text, sets status 5 and asks the update page for the user's mail address. The
    ''' host depends on the language, and for any other language value no request is made.
    ''' </summary>
    Sub CheckForUpdate()
        With frmMain
            Select Case objUserInfo.Sprak
                Case enumSprak.Svenska
                    .lblStatus.Text = "Söker efter uppdateringar..."
                Case enumSprak.Engelska
                    .lblStatus.Text = "Checking for updates..."
            End Select
            .tmrStatusBar.Enabled = True
            iWebUpdaterStatus = 5
            Select Case objUserInfo.Sprak
                Case enumSprak.Engelska
                    .browserUpdater.Navigate("http://www.velvelix.example/cookbook/updates/version.asp?mail=" & objUserInfo.AnvMail)
                Case enumSprak.Svenska
                    .browserUpdater.Navigate("http://www.velvelix-se.example/cookbook/updates/version.asp?mail=" & objUserInfo.AnvMail)
            End Select

        End With
    End Sub

End Module
