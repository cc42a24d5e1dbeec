Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me
            Select Case objUserInfo.Sprak
                Case enumSprak.Engelska
                    .Text = "About " & My.Application.Info.ProductName
                Case enumSprak.Svenska
                    .Text = "Om " & My.Application.Info.ProductName
            End Select
            .lblProduct.Text = My.Application.Info.ProductName
            .lblVersion.Text = "Version " & My.Application.Info.Version.ToString
            .lblCopyright.Text = My.Application.Info.Copyright
            .lblDescription.Text = My.Application.Info.Description
        End With
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class
