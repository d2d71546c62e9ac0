Imports Registras

''' <summary>
''' The photo window that a double-click on a pass row opens.
''' </summary>
Public Class FotoTests
    Inherits Harness

    <Test>
    Public Sub DoubleClickOnPassShowsWorkersPhoto()
        Dim Picture As String = IO.Path.Combine(IO.Path.GetTempPath(), "registras-foto.png")
        Using Photo As New Bitmap(4, 3)
            Photo.Save(Picture, Imaging.ImageFormat.Png)
        End Using
        Exec("update dar set nuotrauka = '" & Picture & "' where darid = 2")
        Exec("insert into proj_valandos (dat, proj_id, darid, nuo) values (curdate(), 1, 2, '08:00')")
        Dim Main As Form1 = Start("IXLARO")
        RefreshToday(Main)
        Main.dgv.CurrentCell = Main.dgv.Rows(0).Cells("nuotrauka")

        Raise(Main, "dgv_CellContentDoubleClick", New DataGridViewCellEventArgs(10, 0))

        Dim Window As Foto = Application.OpenForms.OfType(Of Foto)().Single()
        Assert.That(CType(Window.Controls(0), PictureBox).Image.Size, [Is].EqualTo(New Size(4, 3)))
        Window.Close()
    End Sub
End Class
