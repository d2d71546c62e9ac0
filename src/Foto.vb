''' <summary>
''' Shows the photo of the pass row that was double-clicked in Form1; Form1.picName names the file.
''' </summary>
Public Class Foto
    Inherits Form

    Private ReadOnly Picture As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}

    Public Sub New()
        Me.Text = "Foto"
        Me.Controls.Add(Picture)
    End Sub

    Private Sub Foto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Picture.Image = Image.FromFile(Form1.picName)
    End Sub
End Class
