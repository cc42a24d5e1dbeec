''' <summary>
''' Gates startup behind a trial period whose state lives in a pipe-separated text file,
''' images\star.jpg under sUserPath, holding remaining runs, an expiry date and a third field. Load
''' creates the file with 15 runs and a 10-day expiry if it is absent; otherwise it reads the file
''' and clamps both counts at zero. It then shows the counts in the chosen language and disables OK
''' once either count reaches zero. OK spends one run, enables frmMain and sets the shared bLoad
''' flag before closing, and any other close leaves bLoad False so the application exits.
''' </summary>
Public Class frmLogin
    Private iTestTimes As Integer
    Private iDaysLeft As Integer

    Private Sub frmLogin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        With Me
            ' Cancel and the window's close box also end up here, and only OK sets bLoad first, so
            ' every other path ends the program.
            If bLoad = False Then Application.Exit()
        End With
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        With Me
            If My.Computer.FileSystem.DirectoryExists(sUserPath & "\images") = False Then My.Computer.FileSystem.CreateDirectory(sUserPath & "\images")

            If My.Computer.FileSystem.FileExists(sUserPath & "\images\star.jpg") = True Then
                'Check if testperiod has expired
                Dim sakaX() = Split(My.Computer.FileSystem.ReadAllText(sUserPath & "\images\star.jpg"), "|")
                iTestTimes = sakaX(0)
                If iTestTimes < 0 Then iTestTimes = 0
                ' Counts the days from today to the stored expiry date; an expiry ten days ahead
                ' gives 10, and a past date gives a negative number that the next line clamps to
                ' 0.
                iDaysLeft = DateDiff(DateInterval.Day, Date.Today, CDate("#" & sakaX(1) & "#"))
                If iDaysLeft < 0 Then iDaysLeft = 0
            Else
                ' On the first run this writes 15 runs, an expiry ten days from today and a
                ' trailing 0, matching the values set just below.
                My.Computer.FileSystem.WriteAllText(sUserPath & "\images\star.jpg", "15|" & DateAdd(DateInterval.Day, 10, Date.Today) & "|0", False)
                iTestTimes = 15
                iDaysLeft = 10
            End If

            ' Any other language value leaves the labels and buttons with their designer text.
            Select Case objUserInfo.Sprak
                Case 0 'English
                    .lblDaysLeft.Text = "You have " & iTestTimes & " times left to test the software." & vbCrLf & "Your trialperiod will expire in " & iDaysLeft & " days."
                    .lblOrderLink.Text = "Order your license by clicking this link."
                    .lblRegister.Text = "If you have a licenskey, click the Register-button below to unlock your copy."
                    .cmdCancel.Text = "Cancel"
                    .cmdRegister.Text = "Register"
                Case 1 'Swedish
                    .lblDaysLeft.Text = "Du har " & iTestTimes & " gånger kvar att testa programmet." & vbCrLf & "Din testperiod går ut om " & iDaysLeft & " dagar."
                    .lblOrderLink.Text = "Klicka här för att beställa en licens."
                    .lblRegister.Text = "Om du har en registreringskod, klicka på Registrera-knappen nedan för att låsa upp din version."
                    .cmdCancel.Text = "Avbryt"
                    .cmdRegister.Text = "Registrera"
            End Select

            .Text = Application.ProductName
            .progressBar.Maximum = 15
            .progressBar.Minimum = 0
            ' The bar spans 0 to 15, the starting run count, so it empties as runs are spent.
            .progressBar.Value = iTestTimes
            ' If either count is zero, OK is disabled, leaving only Cancel, the order link or
            ' registration.
            If iTestTimes <= 0 Or iDaysLeft <= 0 Then .cmdOk.Enabled = False
        End With
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        With Me
            .Close()
        End With
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        With Me
            Dim sakaX() = Split(My.Computer.FileSystem.ReadAllText(sUserPath & "\images\star.jpg"), "|")
            ' Relies on implicit string-to-number conversion, so "15" becomes "14". Nothing bounds
            ' the count here; Load clamps the value when it reads it back.
            sakaX(0) = (sakaX(0) - 1).ToString()
            ' Rewrites all three fields, keeping the expiry date and the third field unchanged.
            My.Computer.FileSystem.WriteAllText(sUserPath & "\images\star.jpg", sakaX(0) & "|" & sakaX(1) & "|" & sakaX(2), False)
            frmMain.Enabled = True
            ' Mono passes Enabled on to the main form's window only when it makes the window, and
            ' frmMain's window was made disabled: its window is enabled here too.
            Dim tXplatUI As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI")
            If tXplatUI IsNot Nothing Then tXplatUI.GetMethod("EnableWindow", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, New Object() {frmMain.Handle, True})
            ' Must be set before Close so that FormClosed does not call Application.Exit.
            bLoad = True
            .Close()
        End With
    End Sub

    Private Sub lblOrderLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblOrderLink.LinkClicked
        With Me
            Select Case objUserInfo.Sprak
                Case 0
                    System.Diagnostics.Process.Start("http://www.vendor.example/cookbook/order.asp")
                Case 1
                    System.Diagnostics.Process.Start("http://se.vendor.example/cookbook/order.asp")
            End Select
        End With
    End Sub

    Private Sub cmdRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegister.Click
        With Me
            ' Opens modally; this form stays open behind it, and its counts are not reloaded
            ' afterward.
            frmRegister.ShowDialog()
        End With
    End Sub
End Class
