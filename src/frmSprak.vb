''' <summary>
''' Asks the user to choose English or Swedish: the load handler lists English at index 0 and
''' Svenska at index 1, and both buttons store the choice in objUserInfo.Sprak before closing.
''' </summary>
Public Class frmSprak

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        With Me
            ' Only index 1 means Swedish; any other index, including the preselected 0, falls to
            ' English.
            If .cmbSprak.SelectedIndex = 1 Then
                ' Any exception from showing frmSvenskaRecept is caught, so the dialog still
                ' closes with OK.
                Try
                    objUserInfo.Sprak = enumSprak.Svenska
                    frmSvenskaRecept.ShowDialog()
                Catch ex As Exception
                End Try
                .DialogResult = Windows.Forms.DialogResult.OK
                .Close()
            Else
                objUserInfo.Sprak = enumSprak.Engelska
                .DialogResult = Windows.Forms.DialogResult.OK
                .Close()
            End If
        End With

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        'Välj engelska som standard om programmet avbryts
        objUserInfo.Sprak = enumSprak.Engelska
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmSprak_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            ' Clearing first keeps exactly two items if the form loads again, matching the index
            ' check in OK.
            .cmbSprak.Items.Clear()
            .Text = "FennoZa"
            .lblInfo.Text = "FennoZa is available in both english and swedish. Please choose wich " & _
                            "language you prefer." & vbCrLf & vbCrLf & _
                            "FennoZa finns både på engelska och svenska. Välj det språk du föredrar."
            .cmbSprak.Items.Add("English")
            .cmbSprak.Items.Add("Svenska")
            .cmbSprak.SelectedIndex = 0
        End With
    End Sub
End Class
