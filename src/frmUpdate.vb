''' <summary>
''' Dialog that tells the user an update exists, with its caption and message set in English or
''' Swedish from objUserInfo.Sprak. Its link opens the update page, passing the current version and
''' the language setting as query values.
''' </summary>
Public Class frmUpdate

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmUpdate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            ' Only English and Swedish are handled; any other value keeps the texts set in the
            ' designer.
            Select Case objUserInfo.Sprak
                Case enumSprak.Engelska
                    .lblUpdate.Text = "There is an update available for FennoZa. Click on the link below to download the update."
                    .Text = "Update available"
                Case enumSprak.Svenska
                    .lblUpdate.Text = "Det finns en uppdatering till FennoZa. Klicka på länken nedan för att ladda ner den."
                    .Text = "Uppdatering tillgänglig"
            End Select
        End With
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        With Me
            ' The page gets the running version and language, so it can pick the right download.
            Call Process.Start("http://www.recipes-vendor.example/cookbook/updates/Default.asp?version=" & objUserInfo.CurrentVersion & "&lang=" & objUserInfo.Sprak)
        End With
    End Sub
End Class
