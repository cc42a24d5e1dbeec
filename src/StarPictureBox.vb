''' <summary>
''' The rating stars. Setting ImageLocation loads the picture at once. Mono's PictureBox loads it
''' through a WebClient that refuses a second load while the first still runs, so redrawing the
''' stars twice in one go (a rating shows the recipe again) threw.
''' </summary>
Public Class StarPictureBox
    Inherits PictureBox

    Private sImageLocation As String

    Public Shadows Property ImageLocation() As String
        Get
            Return sImageLocation
        End Get
        Set(ByVal value As String)
            sImageLocation = value
            Using objImage As Image = Image.FromFile(value.Replace("\"c, IO.Path.DirectorySeparatorChar))
                Me.Image = New Bitmap(objImage)
            End Using
        End Set
    End Property
End Class
