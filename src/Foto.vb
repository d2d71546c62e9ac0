''' <summary>
''' Shows the photo of the pass row that was double-clicked in Form1; Form1.picName names the file.
''' An empty name shows nothing, a name of no file the picture box's error image.
''' </summary>
Public Class Foto
    Inherits Form

    Private ReadOnly Picture As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}

    Public Sub New()
        Me.Text = "Foto"
        Me.Controls.Add(Picture)
    End Sub

    Private Sub Foto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Picture.ImageLocation = Form1.picName
    End Sub
End Class
