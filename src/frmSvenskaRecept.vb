''' <summary>
''' Dialog that switches the cookbook to a Swedish recipe database, shared through objRs and
''' objUserInfo. Clicking the get button closes the open database first. If the Swedish file is not
''' yet under My Documents, DownloadRecept fetches it while all three buttons are disabled. The code
''' then points objUserInfo at the file with DbLang 1 and reopens objRs. When a SPIX Kokbok database
''' is found, the user may instead start a helper program to copy those recipes, and the application
''' exits.
''' </summary>
Public Class frmSvenskaRecept

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmSvenskaRecept_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            .lblInnehall.Text = "FennoZa innehåller c:a 1600 recept, men samtliga är skrivna på engelska." & vbCrLf & _
            "Om du hellre vill ha recept skriva på svenska, kan du genom att klicka på knappen nedan ladda ner recept på svenska. Det är dock INTE samma recept som de engelska utan recept från SPIX Kokbok (http://www.spix.nu/kokbok)."
        End With
    End Sub

    Private Sub cmdGetSvenskaRecept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetSvenskaRecept.Click
        'Hämta svenska recept från SPIX Kokbok
        With Me
            Dim strSpixDBPath As String = ""
            Try
                ' The current database is closed before the path changes, so OpenDb later opens
                ' the new file; a failure here is only shown and the switch goes on.
                objRs.CloseDb()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            ' Only a missing file triggers the download; an existing file is reused as is.
            If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\Velvelix\Cookbook\mainswe.rcp") = False Then
                ' Disabling the buttons keeps the user from closing or restarting the dialog while
                ' the download blocks.
                .cmdGetSvenskaRecept.Enabled = False
                .OK_Button.Enabled = False
                .Cancel_Button.Enabled = False
                Try
                    Call DownloadRecept()
                    ' The path and language must be set before OpenDb, which opens whatever
                    ' DatabasPath names.
                    objUserInfo.DatabasPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\Velvelix\Cookbook\mainswe.rcp" : objUserInfo.DbLang = 1
                    objRs.OpenDb()
                    Try
                        ' Each probe is wrapped separately, so a failing check leaves
                        ' strSpixDBPath as it was; a hit in the second probe overrides the first.
                        If My.Computer.FileSystem.FileExists("C:\Program\SPIX Kokbok\dbRcp.mdb") = True Then
                            strSpixDBPath = "D:\Program\SPIX Kokbok\dbRcp.mdb"
                        End If
                    Catch ex As Exception
                        strSpixDBPath = ""
                    End Try
                    Try
                        If My.Computer.FileSystem.FileExists("C:\Program files\SPIX Kokbok\dbRcp.mdb") = True Then
                            strSpixDBPath = "C:\Program files\SPIX Kokbok\dbRcp.mdb"
                        End If
                    Catch ex As Exception
                    End Try
                    If strSpixDBPath <> "" Then
                        If MsgBox("Programmet har hittat en databas för SPIX Kokbok. Vill du föra över (kopiera) recepten från SPIX Kokbok till FennoZa?", MsgBoxStyle.YesNo, "Kopiera recept från SPIX Kokbok") = MsgBoxResult.Yes Then
                            ' The helper receives the new database path and the path of this
                            ' executable as one argument string, separated by slashes; the
                            ' application exits so the helper can work on the files.
                            Shell(Application.StartupPath & "\spkscs.exe /" & objUserInfo.DatabasPath & "/" & Application.StartupPath & "\FennoZa.exe", AppWinStyle.NormalFocus)
                            Application.Exit()
                        End If
                    End If
                    .DialogResult = Windows.Forms.DialogResult.OK
                    .Close()
                Catch ex As Exception
                    MsgBox(ex.Message)
                    ' The database in use is opened again, and the dialog can be used or left.
                    objRs.OpenDb()
                    .cmdGetSvenskaRecept.Enabled = True
                    .OK_Button.Enabled = True
                    .Cancel_Button.Enabled = True
                End Try
            Else
                ' The file already exists, so switching is just repointing and reopening.
                objUserInfo.DatabasPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\Velvelix\Cookbook\mainswe.rcp" : objUserInfo.DbLang = 1
                objRs.OpenDb()
                .DialogResult = Windows.Forms.DialogResult.OK
                .Close()
            End If
        End With
    End Sub

    Public Sub DownloadRecept()
        ' DownloadFile blocks until the whole file is written or an exception is raised.
        Dim webClientObject As New System.Net.WebClient
        With Me
            Try
                webClientObject.DownloadFile("http://www.recipes-vendor.example/files/swe.rcp", My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\Velvelix\Cookbook\mainswe.rcp")
            Catch ex As Exception
                ' The caller shows the error and keeps the database it had.
                Throw
            End Try
        End With
    End Sub
End Class
