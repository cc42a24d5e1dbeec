''' <summary>
''' Registration dialog that shows its labels in English or Swedish, then sends the trimmed e-mail
''' address and licence key to a web service. On a successful answer it writes the licence file and
''' closes; otherwise it stays open.
''' </summary>
Public Class frmRegister

    ''' <summary>
    ''' Sprak 0 selects English and 1 selects Swedish; any other value leaves the designer texts
    ''' unchanged.
    ''' </summary>
    Private Sub frmRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            Select Case objUserInfo.Sprak
                Case 0 'English
                    .Text = "Register"
                    .lblMail.Text = "E-mail address the license is registered to"
                    .lblKey.Text = "License key"
                    .cmdRegister.Text = "Register"
                    .cmdCancel.Text = "Cancel"
                Case 1 'Swedish
                    .Text = "Registrera"
                    .lblMail.Text = "E-postadress som licensen är registrerad på"
                    .lblKey.Text = "Licensnyckel"
                    .cmdRegister.Text = "Registrera"
                    .cmdCancel.Text = "Avbryt"
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Asks the vendor whether the key belongs to the address. Only an answer of exactly "Success"
    ''' registers: images\star.jpg then holds the address as its third field, which frmMain_Load
    ''' reads as the licence.
    ''' </summary>
    Private Sub cmdRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegister.Click
        Dim sAnswer As String = ""
        Dim objWebClient As New System.Net.WebClient
        With Me
            Try
                ' Both fields are escaped so spaces or characters such as & cannot break the query
                ' string; the language number is appended unescaped.
                sAnswer = objWebClient.DownloadString("http://www.velvelix.example/cookbook/_subs/register.asp?mail=" & Uri.EscapeDataString(Trim(.txtMail.Text)) & "&key=" & Uri.EscapeDataString(Trim(.txtKey.Text)) & "&lang=" & objUserInfo.Sprak)
            Catch ex As Exception
                ' Any network or server error becomes an empty answer, which leads to the failure
                ' message below.
                sAnswer = ""
            End Try

            If sAnswer = "Success" Then
                ' Overwrites the file with three fields: "0", today's date and the trimmed
                ' address, without the trailing "|1" that frmMain writes when the licence has
                ' lapsed.
                My.Computer.FileSystem.WriteAllText(sUserPath & "\images\star.jpg", "0|" & Date.Today & "|" & Trim(.txtMail.Text), False)
                Select Case objUserInfo.Sprak
                    Case 0
                        MsgBox("Thank you for registering FennoZa.")
                    Case 1
                        MsgBox("Tack för att du registrerade FennoZa.")
                End Select
                .Close()
            Else
                Select Case objUserInfo.Sprak
                    Case 0
                        MsgBox("The registration failed. Please check your e-mail address and license key.")
                    Case 1
                        MsgBox("Registreringen misslyckades. Kontrollera e-postadressen och licensnyckeln.")
                End Select
            End If
        End With
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
