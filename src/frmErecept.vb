' Lets the user email the recipe shown in frmMain's browser as an HTML message, using SMTP
' settings held in an ERecept object. The form has two docked panels, settings and main, and
' iCurrentPanel records which one is in front. The Show/Hide label switches between them and saves
' the settings when leaving the settings panel. Send is disabled whenever the settings panel is
' showing or the server, port or sender is missing. Sending copies the browser's HTML, adds the
' user's note and a signature, and reports the result in a status label that tmrErecept clears.
Imports System.Net.Mail

Public Class frmErecept
    ''' <summary>
    ''' 0 while the settings panel is in front, 1 while the main panel is; lblShowHide_Click
    ''' branches on it.
    ''' </summary>
    Private iCurrentPanel As Integer
    ''' <summary>
    ''' Supplies the sender, server, port and credentials that fill the settings boxes and build the
    ''' SmtpClient.
    ''' </summary>
    Private objErecept As New ERecept

    Private Sub frmErecept_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            ' Only English and Swedish are handled; any other language value leaves the designer
            ' texts in place.
            Select Case objUserInfo.Sprak
                Case enumSprak.Engelska
                    .Text = "Mail recipe"
                    .cmdSend.Text = "Send"
                    .lblMail.Text = "Your emailadress"
                    .lblMeddelande.Text = "Message"
                    .lblPassword.Text = "Password"
                    .lblToMail.Text = "To (emailadress)"
                    .lblUsername.Text = "Username"
                Case enumSprak.Svenska
                    .Text = "E-posta recept"
                    .cmdSend.Text = "Skicka"
                    .lblMail.Text = "Din epostadress"
                    .lblMeddelande.Text = "Meddelande"
                    .lblPassword.Text = "Lösenord"
                    .lblToMail.Text = "Till (emailadress)"
                    .lblUsername.Text = "Användarnamn"
            End Select

            ' Both panels fill the same area, so BringToFront alone decides which one is visible.
            .pnlMain.Dock = DockStyle.Fill
            .pnlSettings.Dock = DockStyle.Fill
            .statusStripErecept.BackColor = .statusStripErecept.BackColor

            .txtMail.Text = objErecept.From
            .txtSmtp.Text = objErecept.SmtpServer
            .txtPort.Text = CStr(objErecept.Port)
            .txtUserName.Text = objErecept.User
            .txtPassword.Text = objErecept.Pass

            ' Incomplete settings open the form on the settings panel with Send disabled.
            If objErecept.SmtpServer = "" Or objErecept.Port = 0 Or objErecept.From = "" Then
                .cmdSend.Enabled = False
                Select Case objUserInfo.Sprak
                    Case enumSprak.Engelska
                        .lblShowHide.Text = "<< Hide settings >>"
                    Case enumSprak.Svenska
                        .lblShowHide.Text = "<< Dölj inställningar >>"
                End Select
                .pnlSettings.BringToFront()
                iCurrentPanel = 0
            Else
                Select Case objUserInfo.Sprak
                    Case enumSprak.Engelska
                        .lblShowHide.Text = "<< Show settings >>"
                    Case enumSprak.Svenska
                        .lblShowHide.Text = "<< Visa inställningar >>"
                End Select
                .pnlMain.BringToFront()
                iCurrentPanel = 1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Toggles the panels. Leaving the settings panel writes the text boxes back into objErecept
    ''' and saves them. Entering it turns Send off.
    ''' </summary>
    Private Sub lblShowHide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblShowHide.Click
        With Me
            Select Case iCurrentPanel
                Case 0  '// Save settings
                    objErecept.From = DoEscape(.txtMail.Text)
                    objErecept.SmtpServer = DoEscape(.txtSmtp.Text)
                    ' If the port is not a number from 0 to 65535, From and SmtpServer are already
                    ' changed in memory. Nothing is saved, and the settings panel stays open.
                    If IsNumeric(.txtPort.Text) = True AndAlso CDbl(.txtPort.Text) >= System.Net.IPEndPoint.MinPort AndAlso CDbl(.txtPort.Text) <= System.Net.IPEndPoint.MaxPort Then
                        objErecept.Port = CInt(DoEscape(.txtPort.Text))
                    Else
                        Select Case objUserInfo.Sprak
                            Case enumSprak.Engelska
                                MsgBox("You must enter an numeric value for Port.")
                            Case enumSprak.Svenska
                                MsgBox("Du måste ange ett siffervärde för Port.")
                        End Select

                        .txtPort.Focus()
                        Exit Sub
                    End If
                    objErecept.User = DoEscape(.txtUserName.Text)
                    objErecept.Pass = DoEscape(.txtPassword.Text)

                    objErecept.SaveSettings()

                    Select Case objUserInfo.Sprak
                        Case enumSprak.Engelska
                            .lblShowHide.Text = "<< Show settings >>"
                        Case enumSprak.Svenska
                            .lblShowHide.Text = "<< Visa inställningar >>"
                    End Select

                    .pnlMain.BringToFront()
                    iCurrentPanel = 1
                    ' Same rule as in Load. For example, saving port 0 with a server and sender
                    ' filled in still shows the main panel but keeps Send greyed out.
                    If objErecept.SmtpServer = "" Or objErecept.Port = 0 Or objErecept.From = "" Then
                        .cmdSend.Enabled = False
                    Else
                        .cmdSend.Enabled = True
                    End If
                Case 1
                    ' Send stays off while the settings panel is in front; only the saving path in
                    ' Case 0 can turn it back on.
                    .cmdSend.Enabled = False
                    Select Case objUserInfo.Sprak
                        Case enumSprak.Engelska
                            .lblShowHide.Text = "<< Hide settings >>"
                        Case enumSprak.Svenska
                            .lblShowHide.Text = "<< Dölj inställningar >>"
                    End Select

                    .pnlSettings.BringToFront()
                    iCurrentPanel = 0
            End Select
        End With
    End Sub

    ''' <summary>
    ''' An empty recipient box is rejected before any message or client is built; everything else
    ''' runs on the UI thread.
    ''' </summary>
    Private Sub cmdSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        With Me
            If .txtToEpost.Text <> "" Then
                Dim msgMail As New MailMessage()
                Dim sclClient As New SmtpClient(objErecept.SmtpServer, objErecept.Port)
                Dim strMessageBody As String = frmMain.browserRecept.DocumentText
                Select Case objUserInfo.Sprak
                    Case enumSprak.Engelska
                        .lblStatus.Text = "Sending recipe..."
                    Case enumSprak.Svenska
                        .lblStatus.Text = "Skickar recept..."
                End Select
                'Get message
                If .txtMeddelande.Text <> "" Then
                    Dim strMessage As String = "<center>" & vbNewLine
                    strMessage &= "<table width=""90%"" cellpadding=""4"" cellspacing=""4"" border=""0"">" & vbNewLine
                    ' CRLF is first folded to LF so that both CRLF and a bare LF give exactly one
                    ' <br>; for example, "a" CRLF "b" becomes "a<br>b".
                    strMessage &= "<tr><td width=""100%"">" & Replace(Replace(.txtMeddelande.Text, vbNewLine, vbLf), vbLf, "<br>") & "</td></tr>" & vbNewLine
                    strMessage &= "</table>" & vbNewLine
                    ' Start 1 and Count 1 replace only the first <center>. Because strMessage
                    ' itself begins with <center>, the tag is kept and the note table lands right
                    ' after it.
                    strMessageBody = Replace(strMessageBody, "<center>", strMessage, 1, 1)
                End If
                'Get signature
                Dim strMailSignature As String = "</center>" & vbNewLine
                strMailSignature &= "<table align=""center"" width=""90%"" cellpadding=""4"" cellspacing=""4"" border=""0"">" & vbNewLine
                Select Case objUserInfo.Sprak
                    Case enumSprak.Engelska
                        strMailSignature &= "<tr><td align=""center"" width=""100%"">This recipe was sent with <a href=""http://www.recipevendor.example/cookbook/"">FennoZa</a></td></tr>" & vbNewLine
                    Case enumSprak.Svenska
                        strMailSignature &= "<tr><td align=""center"" width=""100%"">Detta recept skickades med <a href=""http://se.recipevendor.example/cookbook/"">FennoZa</a></td></tr>" & vbNewLine
                End Select
                strMailSignature &= "</table>" & vbNewLine
                ' The star images are removed only when no .jpg named after arrRecept(0, 0) exists
                ' in the user's images folder.
                If My.Computer.FileSystem.FileExists(sUserPath & "\images\" & arrRecept(0, 0) & ".jpg") = True Then

                Else
                    '// Remove all img-tags that points to the star.gif
                    strMessageBody = Replace(strMessageBody, "<img border=""0"" src=""" & Application.StartupPath & "/star.gif"" width=""16"" height=""16"">&nbsp;", "")
                End If
                ' No count is given, so every </center> in the body is followed by the signature
                ' table; a page with two of them would get the signature twice.
                strMessageBody = Replace(strMessageBody, "</center>", strMailSignature)

                Try
                    ' An empty or malformed sender makes MailAddress throw. The early exit skips
                    ' enabling tmrErecept, so the "Sending recipe..." status stays up.
                    msgMail.From = New MailAddress(objErecept.From)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    Exit Sub
                End Try
                Try
                    ' Only one recipient is taken. A malformed address is reported and focus
                    ' returns to the box.
                    msgMail.To.Add(New MailAddress(.txtToEpost.Text))
                Catch ex As Exception
                    MsgBox(ex.Message)
                    .txtToEpost.Focus()
                    Exit Sub
                End Try
                ' The subject is the title of the page shown in frmMain's browser.
                msgMail.Subject = frmMain.browserRecept.DocumentTitle
                msgMail.Body = strMessageBody

                ' Needed because the body is the browser's HTML with added tables; as plain text
                ' the tags would show literally.
                msgMail.IsBodyHtml = True

                If My.Computer.FileSystem.FileExists(sUserPath & "\images\" & arrRecept(0, 0) & ".jpg") = True Then
                End If

                ' Credentials are always attached, even when the user name and password are empty.
                sclClient.Credentials = New System.Net.NetworkCredential(objErecept.User, objErecept.Pass)

                Try
                    ' Lets the form repaint the status text before Send blocks the UI thread until
                    ' the server answers or fails.
                    Application.DoEvents()
                    sclClient.Send(msgMail)
                    Select Case objUserInfo.Sprak
                        Case enumSprak.Engelska
                            ' Success is reported on frmMain's status bar, since this form closes
                            ' right after.
                            frmMain.lblStatus.Text = "Recipe sent successfully..."
                        Case enumSprak.Svenska
                            frmMain.lblStatus.Text = "Receptet skickat..."
                    End Select

                    frmMain.tmrStatusBar.Enabled = True
                    .Close()
                Catch ex As Exception
                    ' On failure the exception text stays for 10000 ms (10 s) before the tick
                    ' clears it, and the form stays open for another try.
                    .tmrErecept.Interval = 10000
                    .lblStatus.Text = ex.Message
                End Try

                .tmrErecept.Enabled = True
            Else
                Select Case objUserInfo.Sprak
                    Case enumSprak.Engelska
                        MsgBox("Please enter an valid emailadress.")
                    Case enumSprak.Svenska
                        MsgBox("Vänligen ange en korrekt e-postadress.")
                End Select
                .txtToEpost.Focus()
            End If

        End With
    End Sub

    ''' <summary>
    ''' Clears the status and switches the timer off, so each enabling clears the label once.
    ''' </summary>
    Private Sub tmrErecept_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrErecept.Tick
        With Me
            .lblStatus.Text = ""
            .tmrErecept.Enabled = False
        End With
    End Sub
End Class
